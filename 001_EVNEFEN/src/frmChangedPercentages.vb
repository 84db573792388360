Imports System.Drawing.Printing

''' <summary>
''' Lists children whose subsidy percentage changed and prints the list across as many pages as
''' needed, repeating the title and column headers on each page.
''' </summary>
Public Class frmChangedPercentages

#Region "Decl"
	Protected WithEvents pd As PrintDocument
	Protected Ratio As Single = 0.0
	Protected CurrRow As Integer = 0
#End Region

	Sub New(ByVal arr As ArrayList)

		' This call is required by the designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

		Me.ListView1.Items.Clear()

		'sort arr by childlastname, childfirstname
		arr.Sort(New RowSorter("ChildLastName", "ChildFirstName"))

		Dim dRow As DataRow
		For Each dRow In arr
			' The surname is put in capitals, then the first name is added as given.
			Dim item As New ListViewItem(UCase(dRow("ChildLastName").ToString) & " " & dRow("ChildFirstName").ToString)
			' "##0.00" always shows two decimals and at least one integer digit, so 7.5 shows as
			' "7.50".
			item.SubItems.Add(String.Format("{0:##0.00}", dRow.Item("OriPercentage")))
			item.SubItems.Add(String.Format("{0:##0.00}", dRow.Item("CCBPercentage")))
			Me.ListView1.Items.Add(item)
		Next dRow

	End Sub

	Public Sub Print()
		pd = New PrintDocument
		pd.DocumentName = "Print of Changed Percentages"
		Ratio = 1
		' Printing resumes from CurrRow, so it must go back to 0 or a second print would start
		' where the last one stopped.
		CurrRow = 0
		pd.Print()
	End Sub

	Public Sub PrintPreview()
		pd = New PrintDocument
		pd.DocumentName = "Print of Changed Percentages"
		Ratio = 1
		CurrRow = 0
		Using dlg As New PrintPreviewDialog
			dlg.Document = pd
			dlg.ShowDialog()
		End Using
	End Sub

	Private Sub pd_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles pd.PrintPage
		Dim gfx As Graphics
		gfx = e.Graphics

		' Print the listviewitems within the listview
		' align the text correctly
		' Print the listview header
		' pagination
		Dim l As Integer = 0
		Dim t As Integer = 0

		Dim f As Font = Me.ListView1.Font
		Dim brBlack As Brush = Brushes.Black

		Dim iBottom As Integer = 0
		Dim iSpacing As Integer = 1
		Dim lvsbitem As ListViewItem.ListViewSubItem
		' VB array bounds are upper limits, so these hold Count + 1 slots, one more than there are
		' columns.
		Dim r1(Me.ListView1.Columns.Count) As Integer
		Dim r2(Me.ListView1.Columns.Count) As Integer
		Dim i As Integer = 0
		e.HasMorePages = False
		Dim indx As Integer
		Dim trectangle As RectangleF

		Dim ix As Integer = Me.ListView1.Items.Count
		Dim pgsetting As PageSettings = Me.pd.DefaultPageSettings
		' PaperSize is in hundredths of an inch, so 827 x 1169 is 8.27 x 11.69 inches.
		Dim cus_pagesize As PaperSize = New PaperSize("A4", 827, 1169)
		pgsetting.Margins.Top = 15
		pgsetting.Margins.Bottom = 20
		pgsetting.Margins.Left = 27
		pgsetting.Margins.Right = 27
		pgsetting.PaperSize = cus_pagesize


		' Draw title
		Dim fTitle As Font = New Font("Courier New", 16, FontStyle.Bold)
		Dim taxleft As Integer = Me.pd.DefaultPageSettings.Margins.Left
		Dim tContent As String

		Dim taxtop As Integer = Me.pd.DefaultPageSettings.Margins.Top + 5
		tContent = "Changed Percentages"
		e.Graphics.DrawString(tContent, fTitle, Brushes.DarkRed, CType(taxleft + 80, Single), CType(taxtop, Single))
		Dim pgsettings As PageSettings = Me.pd.DefaultPageSettings
		e.Graphics.DrawLine(Pens.Black, 0, taxtop + 70, e.PageBounds.Width, taxtop + 70)

		fTitle.Dispose()

		' get the top point to begin printing.  Use the height of the measure string for the bottom point of the line
		t = 100

		l = Me.pd.DefaultPageSettings.Margins.Left
		Dim fnt As Font = New Font(f, FontStyle.Bold)

		' Get the header height and draw the line above it.
		For Each hdr As ColumnHeader In Me.ListView1.Columns
			iBottom = CInt(Math.Max(iBottom, gfx.MeasureString(hdr.Text, fnt, hdr.Width).Height))

			r1(i) = l
			r2(i) = hdr.Width


			trectangle = New RectangleF(r1(i), t, r2(i), iBottom)

			' align the text correctly
			Dim sformat As StringFormat = New StringFormat
			If Me.ListView1.Columns.Item(i).TextAlign = HorizontalAlignment.Right Then
				sformat.Alignment = StringAlignment.Far
			ElseIf Me.ListView1.Columns.Item(i).TextAlign = HorizontalAlignment.Center Then
				sformat.Alignment = StringAlignment.Center
			Else
				sformat.Alignment = StringAlignment.Near
			End If

			If trectangle.Width > 0 Then
				gfx.DrawString(hdr.Text, fnt, brBlack, trectangle, sformat)
			End If
			l = l + hdr.Width
			i = i + 1
		Next
		fnt.Dispose()

		t = t + (iBottom + iSpacing)

		gfx.DrawLine(Pens.Black, 0, t, e.PageBounds.Width, t)
		t = t + iSpacing
		Dim ictr As Integer = Me.ListView1.Items.Count - 1
		For indx = Me.CurrRow To ictr
			' create the rect using the y (top point) and the height of the item.
			' does it fit on the page?  If so continue, otherwise goto the bottom
			If t + iBottom + iBottom > e.PageBounds.Height Then

				' The row that did not fit is printed first on the next page.
				Me.CurrRow = indx
				' starting with the row you were trying to print
				e.HasMorePages = True
				Return

			End If

			l = 0
			iBottom = 0
			i = 0

			' run through the columns for this row.
			For Each lvsbitem In Me.ListView1.Items(indx).SubItems
				' A row is as tall as its tallest cell once that cell is wrapped to its column
				' width.
				iBottom = CInt(Math.Max(iBottom, gfx.MeasureString(lvsbitem.Text, f, r2(i)).Height))

				Dim sformat As StringFormat = New StringFormat
				If Me.ListView1.Columns.Item(i).TextAlign = HorizontalAlignment.Right Then
					sformat.Alignment = StringAlignment.Far
				ElseIf Me.ListView1.Columns.Item(i).TextAlign = HorizontalAlignment.Center Then
					sformat.Alignment = StringAlignment.Center
				Else
					sformat.Alignment = StringAlignment.Near
				End If

				'create the rect
				trectangle = New RectangleF(r1(i), t, r2(i), iBottom)

				If trectangle.Width > 0 Then
					gfx.DrawString(lvsbitem.Text, f, brBlack, trectangle, sformat)
				End If
				i = i + 1
			Next

			' bump the top (y position) of the paper increasing the bounds by the spacing value
			t = t + iBottom + iSpacing

		Next
	End Sub

	Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
		Print()
	End Sub

	Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
		Me.Close()
	End Sub

	Private Sub frmChangedPercentages_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

	End Sub
End Class

''' <summary>
''' Compares DataRows by one or two columns, ignoring case.
''' </summary>
Public Class RowSorter
	Implements IComparer

	Dim mCol1 As String
	Dim mCol2 As String

	Sub New(ByVal col1 As String, ByVal col2 As String)
		mCol1 = col1
		mCol2 = col2
	End Sub

	Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer _
	Implements System.Collections.IComparer.Compare
		Dim row1, row2 As DataRow
		row1 = DirectCast(x, DataRow)
		row2 = DirectCast(y, DataRow)

		' The second column only breaks ties, and only when its name is not blank.
		If Trim(mCol2) <> "" Then
			If UCase(row1(mCol1).ToString).CompareTo(UCase(row2(mCol1).ToString)) = 0 Then
				Return UCase(row1(mCol2).ToString).CompareTo(UCase(row2(mCol2).ToString))
			End If
		End If

		Return UCase(row1(mCol1).ToString).CompareTo(UCase(row2(mCol1).ToString))

	End Function

End Class
