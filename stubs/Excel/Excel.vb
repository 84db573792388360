' Stand-in for the Excel interop objects (Microsoft.Office.Interop.Excel) that the program creates:
' an application holding workbooks of sheets of cells, which saves and opens real .xlsx files
' through the MiniExcel package. Written from the callers (Oasis export, sample-data import,
' birthday export): only the members they use.
Imports System.Globalization
Imports System.IO
Imports MiniExcelLibs

Namespace Microsoft.Office.Interop.Excel

    Public Class Application
        Private ReadOnly m_workbooks As Workbooks

        Public Sub New()
            m_workbooks = New Workbooks(Me)
        End Sub

        ''' <summary>
        ''' Excel honours these flags, but here they are only stored and nothing reads them, so
        ''' alerts and screen updating change no behaviour.
        ''' </summary>
        Public Property AlertBeforeOverwriting As Boolean = True
        Public Property DisplayAlerts As Boolean = True
        Public Property Visible As Boolean
        Public Property ScreenUpdating As Boolean = True

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return m_workbooks
            End Get
        End Property

        Public ReadOnly Property ActiveWorkbook As Workbook
            Get
                Return m_workbooks.Active
            End Get
        End Property

        ''' <summary>The sheets of the active workbook.</summary>
        Public ReadOnly Property Worksheets As Sheets
            Get
                Return ActiveWorkbook?.Worksheets
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return Worksheets
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return ActiveWorkbook?.ActiveSheet
            End Get
        End Property

        ''' <summary>
        ''' Quit only drops every workbook from the list. It saves none and asks nothing, whatever
        ''' DisplayAlerts holds, whereas Excel prompts for unsaved workbooks while alerts are on.
        ''' </summary>
        Public Sub Quit()
            m_workbooks.Close()
        End Sub
    End Class

    Public Class Workbooks
        Implements IEnumerable

        Private ReadOnly m_app As Application
        Private ReadOnly m_items As New List(Of Workbook)

        Friend Sub New(app As Application)
            m_app = app
        End Sub

        Friend ReadOnly Property Active As Workbook
            Get
                Return m_items.LastOrDefault()
            End Get
        End Property

        ''' <summary>A new workbook with one empty sheet.</summary>
        Public Function Add(Optional template As Object = Nothing) As Workbook
            Dim wb As New Workbook(m_app, "")
            wb.Worksheets.Add()
            m_items.Add(wb)
            Return wb
        End Function

        ''' <summary>Opens an .xlsx file: every sheet with the values of its cells.</summary>
        Public Function Open(Filename As String, Optional UpdateLinks As Object = Nothing, Optional [ReadOnly] As Object = Nothing) As Workbook
            ' Only the .xlsx format is read, whatever the extension, and only cell values.
            ' UpdateLinks and ReadOnly are ignored, and formulas and formatting are lost, whereas
            ' Excel opens other formats too.
            Dim wb As New Workbook(m_app, Filename)
            Using stream = File.OpenRead(Workbook.LocalPath(Filename))
                For Each name In MiniExcel.GetSheetNames(stream)
                    Dim sheet = wb.Worksheets.Add()
                    sheet.Name = name
                    stream.Position = 0
                    Dim r As Integer = 0
                    For Each row As IDictionary(Of String, Object) In MiniExcel.Query(stream, False, name, ExcelType.XLSX)
                        r += 1
                        For Each kv In row
                            If kv.Value IsNot Nothing Then sheet.SetValue(r, Worksheet.ColumnNumber(kv.Key), kv.Value)
                        Next
                    Next
                    stream.Position = 0
                Next
            End Using
            m_items.Add(wb)
            Return wb
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return m_items.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Object) As Workbook
            Get
                If TypeOf index Is String Then Return m_items.First(Function(w) String.Equals(w.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                Return m_items(CInt(index) - 1)
            End Get
        End Property

        Public Sub Close()
            m_items.Clear()
        End Sub

        Friend Sub Remove(wb As Workbook)
            m_items.Remove(wb)
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_items.GetEnumerator()
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly m_app As Application
        Private m_fullName As String

        Friend Sub New(app As Application, fullName As String)
            m_app = app
            m_fullName = fullName
            Worksheets = New Sheets(Me)
        End Sub

        Public ReadOnly Property Application As Application
            Get
                Return m_app
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets

        Public ReadOnly Property Sheets As Sheets
            Get
                Return Worksheets
            End Get
        End Property

        Public ReadOnly Property ActiveSheet As Object
            Get
                Return Worksheets.Active
            End Get
        End Property

        Public ReadOnly Property FullName As String
            Get
                Return m_fullName
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                ' Every unsaved workbook is named Book1, where Excel numbers them Book1, Book2 and
                ' so on.
                Return If(String.IsNullOrEmpty(m_fullName), "Book1", Path.GetFileName(m_fullName))
            End Get
        End Property

        Public Property Saved As Boolean

        ''' <summary>Writes the workbook as an .xlsx file under the given name, whatever its extension.</summary>
        Public Sub SaveAs(Optional Filename As Object = Nothing, Optional FileFormat As Object = Nothing, Optional Password As Object = Nothing,
                          Optional WriteResPassword As Object = Nothing, Optional ReadOnlyRecommended As Object = Nothing,
                          Optional CreateBackup As Object = Nothing)
            ' FileFormat and the password and backup arguments are ignored, so the file is always
            ' written as .xlsx. An existing file is deleted without the prompt Excel shows while
            ' alerts are on.
            Dim target As String = LocalPath(If(Filename Is Nothing, m_fullName, CStr(Filename)))
            If File.Exists(target) Then File.Delete(target)
            Dim sheets As New Dictionary(Of String, Object)
            For Each ws As Worksheet In Worksheets
                sheets(ws.Name) = ws.RowValues()
            Next
            Dim plain As New OpenXml.OpenXmlConfiguration With {.TableStyles = OpenXml.TableStyles.None, .FreezeRowCount = 0, .AutoFilter = False}
            MiniExcel.SaveAs(target, sheets, False, "Sheet1", ExcelType.XLSX, plain)
            m_fullName = target
            Saved = True
        End Sub

        Public Sub Save()
            SaveAs(m_fullName)
        End Sub

        ''' <summary>A Windows path rooted at a drive ("C:\KMData\x.xls") is taken from this machine's
        ''' root ("/KMData/x.xls"), as Mono's path mapping did; other paths are left as they are.</summary>
        Friend Shared Function LocalPath(name As String) As String
            If Path.DirectorySeparatorChar = "/"c AndAlso name IsNot Nothing AndAlso name.Length > 2 AndAlso Char.IsLetter(name(0)) AndAlso name(1) = ":"c AndAlso (name(2) = "\"c OrElse name(2) = "/"c) Then
                Return "/" & name.Substring(3).Replace("\"c, "/"c)
            End If
            Return name
        End Function

        Public Sub Close(Optional SaveChanges As Object = Nothing, Optional Filename As Object = Nothing, Optional RouteWorkbook As Object = Nothing)
            ' With SaveChanges left out, nothing is saved and nothing is asked, where Excel
            ' prompts for unsaved changes while alerts are on.
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then
                If Filename IsNot Nothing Then SaveAs(Filename) Else Save()
            End If
            m_app.Workbooks.Remove(Me)
        End Sub
    End Class

    Public Class Sheets
        Implements IEnumerable

        Private ReadOnly m_book As Workbook
        Private ReadOnly m_items As New List(Of Worksheet)

        Friend Sub New(book As Workbook)
            m_book = book
        End Sub

        Friend ReadOnly Property Active As Worksheet
            Get
                Return m_items.FirstOrDefault()
            End Get
        End Property

        Public Function Add(Optional Before As Object = Nothing, Optional After As Object = Nothing, Optional Count As Object = Nothing, Optional Type As Object = Nothing) As Worksheet
            ' The sheet is always appended and named by count, and Before, After, Count and Type
            ' are ignored. It does not become active, whereas Excel inserts it before the active
            ' sheet and activates it.
            Dim ws As New Worksheet(m_book) With {.Name = "Sheet" & (m_items.Count + 1).ToString(CultureInfo.InvariantCulture)}
            m_items.Add(ws)
            Return ws
        End Function

        Public ReadOnly Property Count As Integer
            Get
                Return m_items.Count
            End Get
        End Property

        ''' <summary>A sheet by its 1-based position or by its name (any case).</summary>
        Default Public ReadOnly Property Item(index As Object) As Object
            Get
                If TypeOf index Is String Then
                    Dim ws = m_items.FirstOrDefault(Function(w) String.Equals(w.Name, CStr(index), StringComparison.OrdinalIgnoreCase))
                    If ws Is Nothing Then Throw New ArgumentException("There is no sheet named " & CStr(index) & ".")
                    Return ws
                End If
                Return m_items(CInt(index) - 1)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_items.GetEnumerator()
        End Function
    End Class

    Public Class Worksheet
        Private ReadOnly m_book As Workbook
        Private ReadOnly m_cells As New Dictionary(Of Long, Object)
        Private m_maxRow As Integer
        Private m_maxCol As Integer

        Friend Sub New(book As Workbook)
            m_book = book
        End Sub

        Public Property Name As String

        Public ReadOnly Property Parent As Workbook
            Get
                Return m_book
            End Get
        End Property

        ''' <summary>All the cells: Cells(row, column) is one cell.</summary>
        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, 0, 0)
            End Get
        End Property

        ''' <summary>
        ''' Columns and Rows index cell by cell like Cells, so Columns(3) and Rows(3) are both cell
        ''' A3 here, where Excel gives column C and row 3.
        ''' </summary>
        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me, 1, 1, 0, 0)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Me, 1, 1, 0, 0)
            End Get
        End Property

        Public ReadOnly Property UsedRange As Range
            Get
                ' The used range always starts at A1 here, where Excel starts it at the first used
                ' cell.
                Return New Range(Me, 1, 1, m_maxRow, m_maxCol)
            End Get
        End Property

        ''' <summary>A range by its A1 address, e.g. "B3" or "A1:C4".</summary>
        Public ReadOnly Property Range(Cell1 As Object, Optional Cell2 As Object = Nothing) As Range
            Get
                Dim a = ParseAddress(CStr(Cell1).Split(":"c)(0))
                Dim lastText = If(Cell2 IsNot Nothing, CStr(Cell2), CStr(Cell1).Split(":"c).Last())
                Dim b = ParseAddress(lastText)
                Return New Range(Me, a.Item1, a.Item2, b.Item1 - a.Item1 + 1, b.Item2 - a.Item2 + 1)
            End Get
        End Property

        ''' <summary>
        ''' This is empty, so the active sheet stays the first one, unlike Excel.
        ''' </summary>
        Public Sub Activate()
        End Sub

        Private Shared Function ParseAddress(address As String) As Tuple(Of Integer, Integer)
            Dim letters = New String(address.Where(Function(ch) Char.IsLetter(ch)).ToArray())
            Dim digits = New String(address.Where(Function(ch) Char.IsDigit(ch)).ToArray())
            Return Tuple.Create(Integer.Parse(digits, CultureInfo.InvariantCulture), ColumnNumber(letters))
        End Function

        Friend Shared Function ColumnNumber(letters As String) As Integer
            Dim n As Integer = 0
            For Each ch In letters.ToUpperInvariant()
                n = n * 26 + (AscW(ch) - AscW("A"c) + 1)
            Next
            Return n
        End Function

        Friend Shared Function ColumnLetters(number As Integer) As String
            Dim s As String = ""
            While number > 0
                Dim m = (number - 1) Mod 26
                s = ChrW(AscW("A"c) + m) & s
                number = (number - m) \ 26
            End While
            Return s
        End Function

        Private Shared Function CellKey(row As Integer, column As Integer) As Long
            Return CLng(row) * 100000L + column
        End Function

        Friend Function GetValue(row As Integer, column As Integer) As Object
            Dim v As Object = Nothing
            m_cells.TryGetValue(CellKey(row, column), v)
            Return v
        End Function

        Friend Sub SetValue(row As Integer, column As Integer, value As Object)
            Dim k = CellKey(row, column)
            If value Is Nothing OrElse TypeOf value Is DBNull Then
                m_cells.Remove(k)
                Return
            End If
            m_cells(k) = value
            m_maxRow = Math.Max(m_maxRow, row)
            m_maxCol = Math.Max(m_maxCol, column)
        End Sub

        ''' <summary>The sheet's rows for writing: one dictionary per row, keyed by column letters.</summary>
        Friend Function RowValues() As List(Of Dictionary(Of String, Object))
            Dim result As New List(Of Dictionary(Of String, Object))
            For r = 1 To m_maxRow
                Dim row As New Dictionary(Of String, Object)
                For c = 1 To m_maxCol
                    row(ColumnLetters(c)) = GetValue(r, c)
                Next
                result.Add(row)
            Next
            Return result
        End Function
    End Class

    ''' <summary>A block of cells. A range of no size stands for the whole sheet.</summary>
    Public Class Range
        Private ReadOnly m_sheet As Worksheet
        Private ReadOnly m_row As Integer
        Private ReadOnly m_col As Integer
        Private ReadOnly m_rows As Integer
        Private ReadOnly m_cols As Integer

        Friend Sub New(sheet As Worksheet, row As Integer, col As Integer, rows As Integer, cols As Integer)
            m_sheet = sheet
            m_row = row
            m_col = col
            m_rows = rows
            m_cols = cols
        End Sub

        ''' <summary>The cell at (row, column) within this range; setting it sets the cell's value.</summary>
        Default Public Property Item(RowIndex As Object, Optional ColumnIndex As Object = Nothing) As Object
            Get
                Return New Range(m_sheet, m_row + CInt(RowIndex) - 1, m_col + If(ColumnIndex Is Nothing, 1, CInt(ColumnIndex)) - 1, 1, 1)
            End Get
            Set(value As Object)
                Dim cell As New Range(m_sheet, m_row + CInt(RowIndex) - 1, m_col + If(ColumnIndex Is Nothing, 1, CInt(ColumnIndex)) - 1, 1, 1)
                cell.Value = If(TypeOf value Is Range, DirectCast(value, Range).Value, value)
            End Set
        End Property

        Public ReadOnly Property Row As Integer
            Get
                Return m_row
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return m_col
            End Get
        End Property

        ''' <summary>The value of the range's first cell. Text is entered as Excel enters typed text:
        ''' a leading apostrophe keeps it as text, otherwise text that reads as a number becomes one.</summary>
        Public Property Value As Object
            Get
                ' A range of several cells gives only its first cell's value, where Excel gives a
                ' two-dimensional array.
                Return m_sheet.GetValue(m_row, m_col)
            End Get
            Set(value As Object)
                Dim s = TryCast(value, String)
                If s IsNot Nothing Then
                    Dim d As Double
                    If s.StartsWith("'", StringComparison.Ordinal) Then
                        value = s.Substring(1)
                    ElseIf s.Length > 0 AndAlso Double.TryParse(s, NumberStyles.Float, CultureInfo.CurrentCulture, d) Then
                        value = d
                    End If
                End If
                If m_rows <= 1 AndAlso m_cols <= 1 Then
                    m_sheet.SetValue(m_row, m_col, value)
                Else
                    For r = 0 To Math.Max(1, m_rows) - 1
                        For c = 0 To Math.Max(1, m_cols) - 1
                            m_sheet.SetValue(m_row + r, m_col + c, value)
                        Next
                    Next
                End If
            End Set
        End Property

        Public Property Value2 As Object
            Get
                Dim v = Value
                If TypeOf v Is Date Then Return CDate(v).ToOADate()
                Return v
            End Get
            Set(value As Object)
                Me.Value = value
            End Set
        End Property

        Public ReadOnly Property Text As String
            Get
                ' NumberFormat is never applied, so this is the value converted in the current
                ' culture, not the formatted text Excel displays.
                Return Convert.ToString(Value, CultureInfo.CurrentCulture)
            End Get
        End Property

        Public Property NumberFormat As Object

        Public ReadOnly Property Columns As Range
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property EntireColumn As Range
            Get
                Return Me
            End Get
        End Property

        ''' <summary>Column widths follow the content when the file is opened; nothing to do here.</summary>
        Public Function AutoFit() As Object
            Return True
        End Function
    End Class

End Namespace
