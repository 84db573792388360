' Fills a list with five rows of two values each, handed over by the caller, and prints that list
' as a page with a title, column headers and rows. Print and PrintPreview each create a fresh
' PrintDocument in pd and reset CurrRow to 0 before output starts. The PrintPage handler then
' draws one page per call, starting at CurrRow and saving where it stopped when the rows run past
' the page. The print button calls Print directly, so the preview path is used only when
' PrintPreview is called.
Imports System.Drawing.Printing

Public Class frmDisplayVacanciesReturnMessage

    ''' <summary>
    ''' The array is read with indexes starting at 1, so it must allow at least arr(2, 5); a smaller
    ''' array throws here.
    ''' </summary>
    Public Sub New(ByVal arr(,) As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim i As Integer
        Me.ListView1.Items.Clear()
        ' Row i gets arr(1, i) as its first column and arr(2, i) as its second, for exactly rows 1
        ' to 5.
        For i = 1 To 5

            Dim item As New ListViewItem()
            item.Text = arr(1, i)
            item.SubItems.Add(arr(2, i))
            Me.ListView1.Items.Add(item)

        Next

    End Sub

    ''' <summary>
    ''' Declared WithEvents so that each new PrintDocument assigned here is wired to pd_PrintPage
    ''' through its Handles clause.
    ''' </summary>
    Protected WithEvents pd As System.Drawing.Printing.PrintDocument
    Protected Ratio As Single = 0
    Protected CurrRow As Integer = 0

    Sub Print()
        pd = New System.Drawing.Printing.PrintDocument()
        pd.DocumentName = "Vacancies Upload Confirmation"
        Ratio = 1
        ' Setting CurrRow back to 0 makes each print job start at the first list row instead of
        ' where a previous job stopped.
        CurrRow = 0
        pd.Print()
    End Sub

    Sub PrintPreview()
        pd = New System.Drawing.Printing.PrintDocument()
        pd.DocumentName = "Vacancies Upload Confirmation"
        Ratio = 1
        CurrRow = 0
        Dim ppvw As PrintPreviewDialog = New PrintPreviewDialog()
        ppvw.Document = pd
        ppvw.ShowDialog()
        ppvw.Dispose()
        ' Both the dialog and the document are disposed once the preview closes, so each call
        ' needs its own new PrintDocument.
        pd.Dispose()
    End Sub

    ''' <summary>
    ''' Runs once per printed page and keeps no layout between calls except CurrRow, so the title
    ''' and headers are drawn again on every page.
    ''' </summary>
    Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pd.PrintPage
        Dim g As Graphics = e.Graphics

        Dim leftMargin As Integer = 0
        Dim RowNum As Integer
        Dim thisFont As Font = Me.ListView1.Font
        Dim thisBrush As Brush = Brushes.Black
        Dim topMargin As Integer = 0
        Dim rowHeight As Integer = 0
        Dim rowPad As Integer = 1
        ' A VB array bound is an upper index, so these hold Count + 1 entries, which is one more
        ' than the number of columns.
        Dim columnWidths(Me.ListView1.Columns.Count) As Integer
        Dim columnLefts(Me.ListView1.Columns.Count) As Integer
        Dim colNum As Integer = 0
        Dim rfText As RectangleF
        Dim sf As StringFormat
        Dim hdrFont As Font

        'Don't have any more pages unless I prove I do below
        e.HasMorePages = False

        Dim RowCount As Integer = Me.ListView1.Items.Count

        'Now get this party on.
        ' http://msdn.microsoft.com/en-us/library/system.drawing.printing.pagesettings(v=vs.110).aspx
        Dim thisPageSettings As PageSettings = pd.DefaultPageSettings


        Dim thisPaper As PaperSize
        ' PaperSize values are in hundredths of an inch, so 827 by 1169 gives the A4 size of about
        ' 8.27 by 11.69 inches. The margins below use the same unit.
        thisPaper = New PaperSize("A4", 827, 1169)
        thisPageSettings.Margins.Top = 15
        thisPageSettings.Margins.Bottom = 20
        thisPageSettings.Margins.Left = 27
        thisPageSettings.Margins.Right = 27
        thisPageSettings.PaperSize = thisPaper

        Dim TitleFont As Font
        TitleFont = New Font("Courier New", 16, FontStyle.Bold)

        Dim x As Integer = pd.DefaultPageSettings.Margins.Left
        Dim y As Integer = pd.DefaultPageSettings.Margins.Top + 5

        e.Graphics.DrawString("Vacancies Upload Confirmation", TitleFont, Brushes.DarkRed, x + 80, y)

        ' Draw a line
        Dim lPageSettings As PageSettings = pd.DefaultPageSettings
        e.Graphics.DrawLine(Pens.Black, 0, y + 70, e.PageBounds.Width, y + 70)
        TitleFont.Dispose()
        topMargin = 100

        'Next, the column headers.
        leftMargin = pd.DefaultPageSettings.Margins.Left

        hdrFont = New Font(thisFont, FontStyle.Bold)

        For Each clm As ColumnHeader In Me.ListView1.Columns
            ' rowHeight holds the tallest header measured so far, so each header rectangle is only
            ' as tall as the headers to its left and itself.
            rowHeight = Math.Max(rowHeight, g.MeasureString(clm.Text, hdrFont, clm.Width).Height)
            ' The left edges and widths saved here are reused for every data row, which keeps the
            ' cells aligned under their headers.
            columnLefts(colNum) = leftMargin
            columnWidths(colNum) = clm.Width
            rfText = New RectangleF(columnLefts(colNum), topMargin, columnWidths(colNum), rowHeight)
            sf = New StringFormat
            If Me.ListView1.Columns(colNum).TextAlign = HorizontalAlignment.Right Then
                sf.Alignment = StringAlignment.Far
            ElseIf Me.ListView1.Columns(colNum).TextAlign = HorizontalAlignment.Center Then
                sf.Alignment = StringAlignment.Center
            Else
                sf.Alignment = StringAlignment.Near
            End If
            If Not rfText.Width <= 0 Then g.DrawString(clm.Text, hdrFont, thisBrush, rfText, sf)
            leftMargin = leftMargin + clm.Width
            colNum = colNum + 1
        Next
        hdrFont.Dispose()

        ' Move below the header row
        topMargin = topMargin + (rowHeight + rowPad)

        ' Draw a line
        e.Graphics.DrawLine(Pens.Black, 0, topMargin, e.PageBounds.Width, topMargin)

        ' Add on the row-pad after the header
        topMargin = topMargin + (rowPad)

        ' CurrRow carries over from the previous page, so each later page picks up at the first
        ' row that did not fit.
        For RowNum = CurrRow To Me.ListView1.Items.Count - 1

            ' See if this row fits within the printable area
            If topMargin + rowHeight + rowHeight > e.PageBounds.Height Then
                ' No room for another row, so remember where
                ' to continue and set the flag for Has More Pages
                CurrRow = RowNum
                e.HasMorePages = True
                Exit Sub

            Else
                ' Initialize values
                leftMargin = 0
                rowHeight = 0
                colNum = 0
                Dim lvs As ListViewItem.ListViewSubItem
                For Each lvs In Me.ListView1.Items.Item(RowNum).SubItems

                    ' Determine the rowHeight given the 
                    ' contents of this column
                    rowHeight = Math.Max(rowHeight, g.MeasureString(lvs.Text, thisFont, columnWidths(colNum)).Height)

                    ' Define the string format flag.
                    sf = New StringFormat
                    If Me.ListView1.Columns(colNum).TextAlign = HorizontalAlignment.Right Then
                        sf.Alignment = StringAlignment.Far
                    ElseIf Me.ListView1.Columns(colNum).TextAlign = HorizontalAlignment.Center Then
                        sf.Alignment = StringAlignment.Center
                    Else
                        sf.Alignment = StringAlignment.Near
                    End If

                    ' Define the bounding rectangle
                    rfText = New RectangleF(columnLefts(colNum), topMargin, columnWidths(colNum), rowHeight)

                    ' Draw the string into the bounding rectangle.
                    If Not rfText.Width <= 0 Then g.DrawString(lvs.Text, thisFont, thisBrush, rfText, sf)

                    ' Increment the column number before getting
                    ' next cell in the ListView's row.
                    colNum = colNum + 1
                Next

            End If

            ' Move down past this row
            topMargin = topMargin + (rowHeight + rowPad)
        Next

    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Call Print()
    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        Me.Close()
    End Sub

End Class
