' Part of the Crystal Reports stand-in: the plain document a report is written as (title,
' formulas, text objects, then each table's rows), as text, CSV or PDF (PdfSharpCore).
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports PdfSharpCore.Drawing
Imports PdfSharpCore.Pdf

Namespace CrystalDecisions.CrystalReports.Engine

    Friend Class PlainDocument
        Public Property Title As String = ""
        Public ReadOnly Property Formulas As New List(Of KeyValuePair(Of String, String))
        Public ReadOnly Property Texts As New List(Of KeyValuePair(Of String, String))
        Public ReadOnly Property Tables As New List(Of DataTable)

        ''' <summary>A formula that is one quoted string literal gives that string; any other formula its text.</summary>
        Public Shared Function FormulaValue(text As String) As String
            Dim t = If(text, "").Trim()
            For Each q In {"'", """"}
                If t.Length >= 2 AndAlso t.StartsWith(q) AndAlso t.EndsWith(q) Then
                    Dim inner = t.Substring(1, t.Length - 2)
                    If inner.Replace(q & q, "").Contains(q) Then Exit For
                    Return inner.Replace(q & q, q)
                End If
            Next
            Return t
        End Function

        ''' <summary>The tables that hold rows (the rows not deleted).</summary>
        Private Iterator Function FilledTables() As IEnumerable(Of Tuple(Of DataTable, List(Of DataRow)))
            For Each table In Tables
                Dim rows = table.Rows.Cast(Of DataRow)().Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso r.RowState <> DataRowState.Detached).ToList()
                If rows.Count > 0 Then Yield Tuple.Create(table, rows)
            Next
        End Function

        Public Shared Function CellText(value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return ""
            If TypeOf value Is Byte() Then Return "[" & CType(value, Byte()).Length & " bytes]"
            If TypeOf value Is Date Then
                Dim d = CDate(value)
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToString("d", CultureInfo.CurrentCulture), d.ToString("g", CultureInfo.CurrentCulture))
            End If
            Return Convert.ToString(value, CultureInfo.CurrentCulture).Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")
        End Function

        Public Function ToLines() As List(Of String)
            Dim lines As New List(Of String) From {Title, New String("="c, Math.Max(Title.Length, 1))}
            If Formulas.Count > 0 Then
                lines.Add("")
                For Each f In Formulas
                    lines.Add(f.Key & ": " & f.Value)
                Next
            End If
            If Texts.Count > 0 Then
                lines.Add("")
                For Each t In Texts
                    lines.Add(t.Key & ": " & t.Value)
                Next
            End If
            For Each entry In FilledTables()
                Dim table = entry.Item1
                Dim cells = entry.Item2.Select(Function(r) table.Columns.Cast(Of DataColumn)().Select(Function(c) CellText(r(c))).ToArray()).ToList()
                Dim widths = table.Columns.Cast(Of DataColumn)().Select(Function(c, i) Math.Max(c.ColumnName.Length, cells.Select(Function(row) row(i).Length).DefaultIfEmpty(0).Max())).ToArray()
                lines.Add("")
                lines.Add(table.TableName & " (" & cells.Count & " rows)")
                lines.Add(JoinRow(table.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray(), widths))
                lines.Add(String.Join("-+-", widths.Select(Function(w) New String("-"c, w))))
                For Each row In cells
                    lines.Add(JoinRow(row, widths))
                Next
            Next
            Return lines
        End Function

        Private Shared Function JoinRow(values As String(), widths As Integer()) As String
            Return String.Join(" | ", values.Select(Function(v, i) v.PadRight(widths(i)))).TrimEnd()
        End Function

        Public Function ToText() As String
            Return String.Join(Environment.NewLine, ToLines()) & Environment.NewLine
        End Function

        Public Function ToCsv() As String
            Dim sb As New StringBuilder
            sb.AppendLine(CsvLine({Title}))
            For Each f In Formulas.Concat(Texts)
                sb.AppendLine(CsvLine({f.Key, f.Value}))
            Next
            For Each entry In FilledTables()
                Dim table = entry.Item1
                sb.AppendLine()
                sb.AppendLine(CsvLine({table.TableName}))
                sb.AppendLine(CsvLine(table.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName)))
                For Each r In entry.Item2
                    sb.AppendLine(CsvLine(table.Columns.Cast(Of DataColumn)().Select(Function(c) CellText(r(c)))))
                Next
            Next
            Return sb.ToString()
        End Function

        Private Shared Function CsvLine(values As IEnumerable(Of String)) As String
            Return String.Join(",", values.Select(Function(v) If(v.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0, """" & v.Replace("""", """""") & """", v)))
        End Function

        ''' <summary>The text lines on A4 pages in a fixed-width font; long lines wrap.</summary>
        Public Sub WritePdf(fileName As String, landscape As Boolean)
            Const fontSize As Double = 8, margin As Double = 36
            Dim font As New XFont("DejaVu Sans Mono", fontSize, XFontStyle.Regular)
            Using pdf As New PdfDocument()
                pdf.Info.Title = Title
                Dim page As PdfPage = Nothing
                Dim gfx As XGraphics = Nothing
                Dim y As Double = 0, lineHeight As Double = 0, perLine As Integer = 0
                For Each line In ToLines()
                    Dim rest = line
                    Do
                        If page Is Nothing OrElse y + lineHeight > page.Height.Point - margin Then
                            If gfx IsNot Nothing Then gfx.Dispose()
                            page = pdf.AddPage()
                            page.Size = PdfSharpCore.PageSize.A4
                            If landscape Then page.Orientation = PdfSharpCore.PageOrientation.Landscape
                            gfx = XGraphics.FromPdfPage(page)
                            lineHeight = font.GetHeight()
                            perLine = Math.Max(20, CInt(Math.Floor((page.Width.Point - 2 * margin) / gfx.MeasureString("M", font).Width)))
                            y = margin
                        End If
                        Dim part = If(rest.Length > perLine, rest.Substring(0, perLine), rest)
                        rest = rest.Substring(part.Length)
                        If part <> "" Then gfx.DrawString(part, font, XBrushes.Black, New XRect(margin, y, page.Width.Point - 2 * margin, lineHeight), XStringFormats.TopLeft)
                        y += lineHeight
                    Loop While rest <> ""
                Next
                If gfx IsNot Nothing Then gfx.Dispose()
                If pdf.PageCount = 0 Then pdf.AddPage()
                Dim folder = Path.GetDirectoryName(Path.GetFullPath(fileName))
                Directory.CreateDirectory(folder)
                pdf.Save(fileName)
            End Using
        End Sub
    End Class

End Namespace
