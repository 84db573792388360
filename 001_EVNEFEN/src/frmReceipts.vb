Imports System.Data.OleDb

''' <summary>
''' Lists the receipts or refunds by number, date or week within a range of families, and prints
''' them again through modReceipts.PrintAccountReceipts.
''' </summary>
Public Class frmReceipts

    Private Sub frmReceipts_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbSelectBy.Items.AddRange({"Number", "Date", "Week"})
        cmbSelectBy.SelectedIndex = 0
        ' The family name is built as surname, a space, then first name, the same expression
        ' btnList filters on, so the Between range compares matching text. The sort order makes
        ' the first and last entries span every family.
        Dim families = gblDBConnector.GetDataTable("Select GuardiansSurname & ' ' & GuardiansFirstName as FamilyName From Families Where Visible = True Order By GuardiansSurname & ' ' & GuardiansFirstName")
        For Each family As DataRow In families.Rows
            cmbStartFamily.Items.Add($"{family("FamilyName")}")
            cmbEndFamily.Items.Add($"{family("FamilyName")}")
        Next
        If families.Rows.Count > 0 Then
            cmbStartFamily.SelectedIndex = 0
            cmbEndFamily.SelectedIndex = families.Rows.Count - 1
        End If
        txtStart.Text = "1"
        ' The default number range runs from 1 to the highest receipt number.
        txtEnd.Text = $"{NumCheck(gblDBConnector.GetSQLValue("Select Max(ReceiptNo) From Receipt"))}"
    End Sub

    ''' <summary>
    ''' Also runs when the receipts/refunds option changes, so in Number mode the upper limit is
    ''' read from the right table.
    ''' </summary>
    Private Sub cmbSelectBy_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbSelectBy.SelectedIndexChanged, rdoReceipts.CheckedChanged
        Select Case cmbSelectBy.Text
            Case "Date"
                ' The escaped slashes keep "/" literal whatever date separator the culture uses.
                txtStart.Text = Today.AddDays(-7).ToString("dd\/MM\/yyyy")
                txtEnd.Text = Today.ToString("dd\/MM\/yyyy")
            Case "Week"
                ' The start week is the centre's current week moved by -4 through AddToYW.
                txtStart.Text = clsYearWeekDates.AddToYW(clsCentreDetails.CentreYearWeek, -4)
                txtEnd.Text = clsCentreDetails.CentreYearWeek
            Case Else
                txtStart.Text = "1"
                txtEnd.Text = $"{NumCheck(gblDBConnector.GetSQLValue(If(rdoReceipts.Checked, "Select Max(ReceiptNo) From Receipt", "Select Max(RefundNo) From Refunds")))}"
        End Select
    End Sub

    ''' <summary>
    ''' The option name PrintAccountReceipts takes, e.g. ReceiptByNumber is "ReceiptByReceipt".
    ''' </summary>
    Private ReadOnly Property PrintOption As String
        Get
            ' For example, refunds selected by Date give "RefundByDate".
            Dim kind = If(rdoReceipts.Checked, "Receipt", "Refund")
            Select Case cmbSelectBy.Text
                Case "Date" : Return kind & "ByDate"
                Case "Week" : Return kind & "ByWeek"
                Case Else : Return kind & "By" & kind
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Number mode is not checked here; btnList reads the text through Val, and butPrint passes it
    ''' on as text.
    ''' </summary>
    Private Function ValidateRange() As Boolean
        Select Case cmbSelectBy.Text
            Case "Date"
                If Not IsDate(txtStart.Text) OrElse Not IsDate(txtEnd.Text) Then
                    MsgBox("Enter valid start and end dates", vbOKOnly, "Receipts")
                    Return False
                End If
            Case "Week"
                ' Both weeks are validated together, and the error shows if either one fails.
                If Not clsYearWeekDates.ValidateYearWeek({Trim(txtStart.Text), Trim(txtEnd.Text)}) Then
                    MsgBox("Not a Valid Week Number", vbOKOnly, "Year Week Number")
                    Return False
                End If
        End Select
        Return True
    End Function

    ''' <summary>
    ''' One row per receipt (or refund) in the range, for the families in the range.
    ''' </summary>
    Private Sub btnList_Click(sender As Object, e As EventArgs) Handles btnList.Click
        If Not ValidateRange() Then Exit Sub
        Dim table = If(rdoReceipts.Checked, "Receipt", "Refunds")
        Dim number = If(rdoReceipts.Checked, "ReceiptNo", "RefundNo")
        Dim dated = If(rdoReceipts.Checked, "ReceiptDate", "RefundDate")
        ' Table and column names come from fixed strings, never from user text, so only the range
        ' values travel as parameters. Refunds by Week, for example, filter on "r.YearWeek".
        Dim filter = "r." & If(cmbSelectBy.Text = "Date", dated, If(cmbSelectBy.Text = "Week", "YearWeek", number))
        Dim list As New DataTable
        Using da As New OleDbDataAdapter($"Select r.{number} as [Number], r.{dated} as [Date], r.YearWeek, f.GuardiansSurname & ' ' & f.GuardiansFirstName as FamilyName, r.TotalAmount, r.Description " &
                                         $"From {table} as r Inner Join Families as f On f.FamilyGuid = r.FamilyGuid " &
                                         $"Where {filter} Between ? And ? And f.GuardiansSurname & ' ' & f.GuardiansFirstName Between ? And ? Order By r.{number}", gblConnectionString)
            ' Parameters follow the order of the question marks: the range first, then the two
            ' family names.
            Select Case cmbSelectBy.Text
                Case "Date"
                    da.SelectCommand.Parameters.Add("@Start", OleDbType.Date).Value = CDate(txtStart.Text)
                    da.SelectCommand.Parameters.Add("@End", OleDbType.Date).Value = CDate(txtEnd.Text)
                Case "Week"
                    da.SelectCommand.Parameters.AddWithValue("@Start", Trim(txtStart.Text))
                    da.SelectCommand.Parameters.AddWithValue("@End", Trim(txtEnd.Text))
                Case Else
                    ' Val reads leading digits, so "12abc" becomes 12 and non-numeric text becomes
                    ' 0.
                    da.SelectCommand.Parameters.AddWithValue("@Start", CInt(Val(txtStart.Text)))
                    da.SelectCommand.Parameters.AddWithValue("@End", CInt(Val(txtEnd.Text)))
            End Select
            ' Family names are compared as text, so the range is alphabetical and includes both
            ' ends.
            da.SelectCommand.Parameters.AddWithValue("@StartFamily", cmbStartFamily.Text)
            da.SelectCommand.Parameters.AddWithValue("@EndFamily", cmbEndFamily.Text)
            da.Fill(list)
        End Using
        grdReceipts.DataSource = list
        grdReceipts.Columns("TotalAmount").DefaultCellStyle.Format = "N2"
    End Sub

    Private Sub grdReceipts_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles grdReceipts.CellDoubleClick
        ' A double-click on the header row has index -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        Dim number = $"{grdReceipts.Rows(e.RowIndex).Cells("Number").Value}"
        Dim family = $"{grdReceipts.Rows(e.RowIndex).Cells("FamilyName").Value}"
        Dim kind = If(rdoReceipts.Checked, "Receipt", "Refund")
        ' Prints a single receipt or refund by making the start and end number the same, and the
        ' start and end family the same.
        modReceipts.PrintAccountReceipts(kind & "By" & kind, number, number, family, family)
    End Sub

    Private Sub butPrint_Click(sender As Object, e As EventArgs) Handles butPrint.Click
        If Not ValidateRange() Then Exit Sub
        ' Prints the same range and families that the list uses, after the same validation.
        modReceipts.PrintAccountReceipts(PrintOption, Trim(txtStart.Text), Trim(txtEnd.Text), cmbStartFamily.Text, cmbEndFamily.Text)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
