' Edits one saved layout record, named for custom landscape rolls, through a single-row grid bound
' to a table that an OleDb adapter fills. The constructor makes sure that row exists and writes
' back normalised values. The Load event then sizes and shades the grid columns from the stored
' widths. A cell click copies that column's heading and width into the text boxes. Save writes
' them back to the row, pushes the change to the database and redraws the column and the running
' width total.
Imports System.Data.OleDb
Public Class frmCustomRollSetup
    Dim dsCustomReportDataset As New DataSet
    Dim dtCustomReportDataTable As New DataTable
    Dim adpCustomReportTableAdapter As OleDbDataAdapter 'oleDataAdapter for datagrid
    ''' <summary>
    ''' Holds the key chosen by the last cell click ("Childs Name" or "Header1" to "Header8");
    ''' butSave_Click reads it to decide which heading and width fields to write.
    ''' </summary>
    Dim SelectedHeader As String = ""
    Dim ChangingWidth As Boolean = False
    Dim FirstFormLoad As Boolean = True
    Dim DetailsRowHeight As Integer = 350

    Sub New()
        InitializeComponent()
        Dim Conn As New OleDbConnection(gblConnectionString)
        adpCustomReportTableAdapter = New OleDbDataAdapter("Select * from CustomReports Where Name = '" & "Custom Rolls Landscape" & "'", Conn)
        adpCustomReportTableAdapter.Fill(dtCustomReportDataTable)
        dsCustomReportDataset.Tables.Add(dtCustomReportDataTable)
        ' The command builder generates the insert and update commands from the select, so the
        ' adapter's Update calls later in this class can write the row back.
        Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(adpCustomReportTableAdapter)
        ' With no stored record, a default row is only added to the in-memory table; it reaches
        ' the database on the first successful save.
        If dtCustomReportDataTable.Rows.Count = 0 Then
            Dim customRow As DataRow = dtCustomReportDataTable.NewRow()
            customRow("Name") = "Custom Rolls Landscape"
            customRow("Heading1") = "Type Heading Here .."
            customRow("FirstColumnWidth") = 50
            customRow("FirstColumn") = "Childs Name"
            customRow("RowHeight") = 350
            dtCustomReportDataTable.Rows.Add(customRow)
        Else
            With dtCustomReportDataTable.Rows(0)
                .BeginEdit()
                .Item("Name") = "Custom Rolls Landscape"

                ' A missing or zero row height is reset to 350, so LoadData shows a non-zero
                ' height.
                If NumCheck(.Item("RowHeight")) = 0 Then
                    .Item("RowHeight") = 350
                End If

                .EndEdit()
                ' Writes the normalised row straight away, then AcceptChanges so that later saves
                ' send only the user's own edits.
                adpCustomReportTableAdapter.Update(dtCustomReportDataTable) 'update the oledataadapter
                dtCustomReportDataTable.AcceptChanges() 'update the table
            End With
        End If
        ' Columns come from the designer; with auto-generation on, every database field would also
        ' appear as a column.
        DataGridView1.AutoGenerateColumns = False 'stops further columns being created
        DataGridView1.DataSource = dsCustomReportDataset 'sets the datasource to the dataset
        DataGridView1.DataMember = dtCustomReportDataTable.TableName.ToString() 'sets the data member of the datasource to first table
    End Sub


    Private Sub frmCustomRollSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        LoadData()
    End Sub
    Private Sub butSave_Click(sender As Object, e As EventArgs) Handles butSave.Click
        Dim drCustomerDataRow As DataRow = dtCustomReportDataTable.Rows(0)
        Dim column As Integer = 0
        Dim ColumnWidth As Integer = NumCheck(txtWidth.Text)
        ChangingWidth = False
        drCustomerDataRow.BeginEdit()
        ' If no cell has been clicked yet, no case matches and column stays 0, so only the row
        ' height is saved and cell 0 is recoloured.
        Select Case SelectedHeader
            Case "Childs Name"
                column = 1
                drCustomerDataRow.Item("FirstColumnWidth") = NumCheck(txtWidth.Text)
            Case "Header1"
                column = 2
                drCustomerDataRow.Item("Heading1") = txtHeading.Text
                drCustomerDataRow.Item("Width1") = NumCheck(txtWidth.Text)
            Case "Header2"
                column = 3
                drCustomerDataRow.Item("Heading2") = txtHeading.Text
                drCustomerDataRow.Item("Width2") = NumCheck(txtWidth.Text)
            Case "Header3"
                column = 4
                drCustomerDataRow.Item("Heading3") = txtHeading.Text
                drCustomerDataRow.Item("Width3") = NumCheck(txtWidth.Text)
            Case "Header4"
                column = 5
                drCustomerDataRow.Item("Heading4") = txtHeading.Text
                drCustomerDataRow.Item("Width4") = NumCheck(txtWidth.Text)
            Case "Header5"
                column = 6
                drCustomerDataRow.Item("Heading5") = txtHeading.Text
                drCustomerDataRow.Item("Width5") = NumCheck(txtWidth.Text)
            Case "Header6"
                column = 7
                drCustomerDataRow.Item("Heading6") = txtHeading.Text
                drCustomerDataRow.Item("Width6") = NumCheck(txtWidth.Text)
            Case "Header7"
                column = 8
                drCustomerDataRow.Item("Heading7") = txtHeading.Text
                drCustomerDataRow.Item("Width7") = NumCheck(txtWidth.Text)
            Case "Header8"
                column = 9
                drCustomerDataRow.Item("Heading8") = txtHeading.Text
                drCustomerDataRow.Item("Width8") = NumCheck(txtWidth.Text)
        End Select

        ' The height box is in tenths of the stored value: typing 35 stores 350, and LoadData
        ' divides by 10 to show 35 again.
        drCustomerDataRow.Item("RowHeight") = NumCheck(txtHeight.Text) * 10
        drCustomerDataRow.EndEdit()
        If NumCheck(txtWidth.Text) = 0 Then
            DataGridView1.Rows(0).Cells(column).Style.BackColor = Color.LightGray
        Else
            DataGridView1.Rows(0).Cells(column).Style.BackColor = Color.White

        End If
        ' On screen a width unit is 3 pixels, so a width of 40 gives a 120-pixel column; a zero
        ' width is drawn 30 pixels wide and greyed as unused.
        DataGridView1.Columns(column).Width = IIf(ColumnWidth = 0, 30, ColumnWidth * 3)
        ' A failed update is reported but not retried, and AcceptChanges is skipped, so the row
        ' keeps its pending changes for the next save.
        Try
            adpCustomReportTableAdapter.Update(dtCustomReportDataTable)
            dtCustomReportDataTable.AcceptChanges()
        Catch ex As Exception
            MessageBox.Show("The settings could not be saved." & vbCrLf & ex.Message, "Save", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Lets the grid finish repainting before the selection is moved to the column just saved.
        Application.DoEvents()
        DataGridView1.Rows(0).Cells(1).Selected = False
        DataGridView1.Rows(0).Cells(column).Selected = True
        ' The total is recalculated from the grid cells after the save rather than from the text
        ' box.
        lblTotalWidth.Text = DisplayTotalWidth()
        If NumCheck(lblTotalWidth.Text) > 250 Then
            lblTotalWidth.ForeColor = Color.Red
        Else
            lblTotalWidth.ForeColor = Color.Black
        End If
    End Sub
    Private Sub DataGridView1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Clicks on the header row or on column 0 are ignored.
        If e.RowIndex < 0 Or e.ColumnIndex < 1 Then Exit Sub
        ' The first column's heading is fixed text, so the heading box is disabled and only its
        ' width can be changed.
        If e.ColumnIndex = 1 Then
            Dim width As Object = NumCheck(DataGridView1.Rows(e.RowIndex).Cells("FirstColumnWidth").Value)
            Dim header As Object = "Childs Name"
            txtHeading.Text = dbNullCheck(header)
            txtHeading.Enabled = False
            SelectedHeader = "Childs Name"
            txtWidth.Text = width

        ElseIf e.ColumnIndex <= 9 Then
            txtHeading.Enabled = True
            Dim header As Object = DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
            ' Widths sit 8 cells to the right of their headings: clicking column 3 (Header2) reads
            ' its width from cell 11.
            Dim width As Object = NumCheck(DataGridView1.Rows(e.RowIndex).Cells(e.ColumnIndex + 8).Value)
            Select Case e.ColumnIndex
                Case 1
                    SelectedHeader = "Childs Name"
                Case 2
                    SelectedHeader = "Header1"
                Case 3
                    SelectedHeader = "Header2"
                Case 4
                    SelectedHeader = "Header3"
                Case 5
                    SelectedHeader = "Header4"
                Case 6
                    SelectedHeader = "Header5"
                Case 7
                    SelectedHeader = "Header6"
                Case 8
                    SelectedHeader = "Header7"
                Case 9
                    SelectedHeader = "Header8"
            End Select
            txtHeading.Text = dbNullCheck(header)
            txtWidth.Text = width
        End If
    End Sub
    ''' <summary>
    ''' Assumes row 0 exists, which the constructor guarantees by adding a default row when none is
    ''' stored.
    ''' </summary>
    Private Sub LoadData()
        DataGridView1.Columns("FirstColumn").HeaderText = "Childs Name"

        ' A zero first-column width falls back to 90 pixels, which matches the 30 units of a
        ' default column at 3 pixels each.
        If NumCheck(DataGridView1.Rows(0).Cells("FirstColumnWidth").Value) = 0 Then
            DataGridView1.Columns("FirstColumn").Width = 90
        Else
            DataGridView1.Columns("FirstColumn").Width = NumCheck(DataGridView1.Rows(0).Cells("FirstColumnWidth").Value) * 3
        End If
        DataGridView1.Rows(0).Cells("FirstColumn").Style.BackColor = Color.LightGray
        ' Heading cells 2 to 9 pair with width cells 10 to 17; a heading with a zero width is
        ' shaded grey and shown narrow.
        For i As Integer = 2 To 9
            If NumCheck(DataGridView1.Rows(0).Cells(i + 8).Value) = 0 Then
                DataGridView1.Rows(0).Cells(i).Style.BackColor = Color.LightGray
                DataGridView1.Columns(i).Width = 30

            Else
                DataGridView1.Rows(0).Cells(i).Style.BackColor = Color.White
                DataGridView1.Columns(i).Width = NumCheck(DataGridView1.Rows(0).Cells(i + 8).Value) * 3
            End If

        Next

        txtHeight.Height = NumCheck(DataGridView1.Rows(0).Cells("RowHeight").Value)
        ' Shows the stored height divided by 10, reversing the multiply done on save.
        txtHeight.Text = NumCheck(DataGridView1.Rows(0).Cells("RowHeight").Value / 10)

        lblTotalWidth.Text = DisplayTotalWidth()
        If NumCheck(lblTotalWidth.Text) > 250 Then
            lblTotalWidth.ForeColor = Color.Red
        Else
            lblTotalWidth.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Adds the stored width units, not pixels, of the first column and all eight heading columns;
    ''' for example 50 plus eight widths of 25 gives 250, which is still shown in black, while any
    ''' larger total turns red.
    ''' </summary>
    Private Function DisplayTotalWidth() As Integer
        Dim width As Integer = NumCheck(DataGridView1.Rows(0).Cells("FirstColumnWidth").Value)
        For i As Integer = 2 To 9
            width += NumCheck(DataGridView1.Rows(0).Cells(i + 8).Value)
        Next
        Return width
    End Function
End Class
