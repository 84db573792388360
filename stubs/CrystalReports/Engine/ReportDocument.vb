' Stands in for ReportDocument and ReportClass of CrystalDecisions.CrystalReports.Engine (Crystal
' Reports runtime, not to be had here). A report keeps what the program hands it (data source,
' formula texts, section and object settings); Export, ExportToDisk and PrintToPrinter write that
' content as a plain document (see PlainDocument), and the viewer control shows it.
Imports System.ComponentModel
Imports System.IO
Imports System.Reflection
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        Private mDataSource As Object
        Private mDefinition As ReportDefinition

        Public ReadOnly Property DataDefinition As New DataDefinition
        Public ReadOnly Property ExportOptions As New ExportOptions
        Public ReadOnly Property PrintOptions As New PrintOptions

        Public ReadOnly Property ReportDefinition As ReportDefinition
            Get
                If mDefinition Is Nothing Then
                    mDefinition = New ReportDefinition
                    LoadLayout(mDefinition)
                End If
                Return mDefinition
            End Get
        End Property

        ''' <summary>Builds the sections and objects of the report; a plain document has none.</summary>
        Friend Overridable Sub LoadLayout(definition As ReportDefinition)
        End Sub

        ''' <summary>The name the document is titled with.</summary>
        Friend Overridable ReadOnly Property ReportName As String
            Get
                Return "Report"
            End Get
        End Property

        ''' <summary>The data is kept by reference and read when the report is written.</summary>
        Public Sub SetDataSource(dataSet As DataSet)
            mDataSource = dataSet
        End Sub

        Public Sub SetDataSource(dataTable As DataTable)
            mDataSource = dataTable
        End Sub

        Public Sub SetDataSource(enumerable As IEnumerable)
            mDataSource = enumerable
        End Sub

        ''' <summary>The report reads its data when it is written, so there is nothing cached to drop.</summary>
        Public Sub Refresh()
        End Sub

        Public Sub Close()
            mDataSource = Nothing
        End Sub

        ''' <summary>Writes the report where ExportOptions say.</summary>
        Public Sub Export()
            If ExportOptions.ExportDestinationType <> ExportDestinationType.DiskFile Then
                Throw New InvalidOperationException("Export destination not supported: " & ExportOptions.ExportDestinationType.ToString())
            End If
            Dim disk = TryCast(ExportOptions.DestinationOptions, DiskFileDestinationOptions)
            If disk Is Nothing OrElse String.IsNullOrEmpty(disk.DiskFileName) Then
                Throw New InvalidOperationException("No export file name given.")
            End If
            ExportToDisk(ExportOptions.ExportFormatType, disk.DiskFileName)
        End Sub

        Public Sub ExportToDisk(formatType As ExportFormatType, fileName As String)
            Dim doc = BuildDocument()
            Select Case formatType
                Case ExportFormatType.PortableDocFormat
                    doc.WritePdf(fileName, PrintOptions.PaperOrientation = PaperOrientation.Landscape)
                Case ExportFormatType.Text
                    File.WriteAllText(fileName, doc.ToText())
                Case ExportFormatType.CharacterSeparatedValues
                    File.WriteAllText(fileName, doc.ToCsv())
                Case Else
                    Throw New InvalidOperationException("Export format not supported: " & formatType.ToString())
            End Select
        End Sub

        ''' <summary>
        ''' Prints into the folder that stands for the printer: PRINTER_FOLDER (or the temp folder's
        ''' "printer"), one subfolder per printer name, one text file per copy.
        ''' </summary>
        Public Sub PrintToPrinter(nCopies As Integer, collated As Boolean, startPageN As Integer, endPageN As Integer)
            Dim root = Environment.GetEnvironmentVariable("PRINTER_FOLDER")
            If String.IsNullOrEmpty(root) Then root = Path.Combine(Path.GetTempPath(), "printer")
            Dim printer = If(String.IsNullOrEmpty(PrintOptions.PrinterName), "Default", PrintOptions.PrinterName)
            For Each c In Path.GetInvalidFileNameChars()
                printer = printer.Replace(c, "_"c)
            Next
            Dim folder = Path.Combine(root, printer)
            Directory.CreateDirectory(folder)
            Dim text = BuildDocument().ToText()
            Dim stamp = DateTime.Now.ToString("yyyyMMdd-HHmmss-fff")
            For copy = 1 To Math.Max(1, nCopies)
                File.WriteAllText(Path.Combine(folder, ReportName & "-" & stamp & "-" & copy & ".txt"), text)
            Next
        End Sub

        ''' <summary>The content as the viewer shows it.</summary>
        Friend Function ToText() As String
            Return BuildDocument().ToText()
        End Function

        Private Function BuildDocument() As PlainDocument
            Dim doc As New PlainDocument With {.Title = ReportName}
            For Each f As FormulaFieldDefinition In DataDefinition.FormulaFields
                doc.Formulas.Add(New KeyValuePair(Of String, String)(f.Name, PlainDocument.FormulaValue(f.Text)))
            Next
            For Each o As ReportObject In ReportDefinition.ReportObjects
                Dim t = TryCast(o, TextObject)
                If t IsNot Nothing AndAlso Not t.ObjectFormat.EnableSuppress AndAlso t.Text <> "" Then
                    doc.Texts.Add(New KeyValuePair(Of String, String)(t.Name, t.Text))
                End If
            Next
            doc.Tables.AddRange(DataTables())
            Return doc
        End Function

        Private Function DataTables() As IEnumerable(Of DataTable)
            If TypeOf mDataSource Is DataSet Then Return CType(mDataSource, DataSet).Tables.Cast(Of DataTable)()
            If TypeOf mDataSource Is DataTable Then Return {CType(mDataSource, DataTable)}
            If TypeOf mDataSource Is IEnumerable Then Return {ListToTable(CType(mDataSource, IEnumerable))}
            Return {}
        End Function

        ''' <summary>A list of objects becomes one table: a column per public property.</summary>
        Private Shared Function ListToTable(items As IEnumerable) As DataTable
            Dim table As DataTable = Nothing
            Dim props As PropertyInfo() = Nothing
            For Each item In items
                If TypeOf item Is DataRow Then
                    Dim row = CType(item, DataRow)
                    If table Is Nothing Then table = row.Table.Clone()
                    table.ImportRow(row)
                    Continue For
                End If
                If table Is Nothing Then
                    table = New DataTable(item.GetType().Name)
                    props = item.GetType().GetProperties(BindingFlags.Public Or BindingFlags.Instance).Where(Function(p) p.GetIndexParameters().Length = 0).ToArray()
                    For Each p In props
                        table.Columns.Add(p.Name, If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType))
                    Next
                End If
                table.Rows.Add(props.Select(Function(p) If(p.GetValue(item), DBNull.Value)).ToArray())
            Next
            Return If(table, New DataTable("List"))
        End Function
    End Class

    ''' <summary>
    ''' A report class of the program. Its Section properties name its sections, in the order they
    ''' are declared; the objects its callers look up are added with AddReportObjects.
    ''' </summary>
    Public Class ReportClass
        Inherits ReportDocument

        Public Overridable Property ResourceName As String = ""
        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property FullResourceName As String = ""

        Private ReadOnly mObjects As New List(Of Tuple(Of String, ReportObject))

        Friend Overrides ReadOnly Property ReportName As String
            Get
                Dim name = Path.GetFileNameWithoutExtension(If(ResourceName, ""))
                Return If(name = "", [GetType]().Name, name)
            End Get
        End Property

        ''' <summary>
        ''' Adds report objects of kind T by name to a section (Nothing: the objects are known to the
        ''' report but not which section holds them). There is no .rpt layout to read them from.
        ''' </summary>
        Protected Sub AddReportObjects(Of T As {ReportObject, New})(sectionName As String, ParamArray names As String())
            For Each n In names
                Dim obj As New T With {.Name = n}
                mObjects.Add(Tuple.Create(sectionName, CType(obj, ReportObject)))
            Next
        End Sub

        Friend Overrides Sub LoadLayout(definition As ReportDefinition)
            Dim sectionProps = [GetType]().GetProperties(BindingFlags.Public Or BindingFlags.Instance) _
                .Where(Function(p) p.PropertyType Is GetType(Section) AndAlso p.GetIndexParameters().Length = 0) _
                .OrderBy(Function(p) p.MetadataToken).ToList()
            For i = 1 To sectionProps.Count
                definition.Sections.Add(New Section)
            Next
            ' Each Section property returns its section by index: that section takes its name.
            For Each p In sectionProps
                CType(p.GetValue(Me), Section).Name = p.Name
            Next
            For Each entry In mObjects
                If entry.Item1 IsNot Nothing Then definition.Sections(entry.Item1).ReportObjects.Add(entry.Item2)
                definition.ReportObjects.Add(entry.Item2)
            Next
        End Sub
    End Class

    Public Class DataDefinition
        Public ReadOnly Property FormulaFields As New FormulaFieldDefinitions
    End Class

    ''' <summary>The formulas the program sets, kept by name in the order first set.</summary>
    Public Class FormulaFieldDefinitions
        Implements IEnumerable

        Private ReadOnly mItems As New List(Of FormulaFieldDefinition)

        Default Public ReadOnly Property Item(name As String) As FormulaFieldDefinition
            Get
                Dim f = mItems.FirstOrDefault(Function(x) String.Equals(x.Name, name, StringComparison.OrdinalIgnoreCase))
                If f Is Nothing Then
                    f = New FormulaFieldDefinition(name)
                    mItems.Add(f)
                End If
                Return f
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As FormulaFieldDefinition
            Get
                Return mItems(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return mItems.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return mItems.GetEnumerator()
        End Function
    End Class

    Public Class FormulaFieldDefinition
        Friend Sub New(name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
        ''' <summary>The formula's text, e.g. a quoted string 'Centre'.</summary>
        Public Property Text As String = ""

        Public ReadOnly Property FormulaName As String
            Get
                Return "{@" & Name & "}"
            End Get
        End Property
    End Class

    Public Class PrintOptions
        Public Property PaperOrientation As PaperOrientation = PaperOrientation.DefaultPaperOrientation
        Public Property PrinterName As String = ""
    End Class

End Namespace
