''' <summary>Input into a GridEX (or other) grid through the DataGridView it shows, as a user's typing and picking would.</summary>
Public Module GridInput

    Public Function Cells(grid As Control) As DataGridView
        Return grid.Controls.OfType(Of DataGridView)().First(Function(v) v.Visible)
    End Function

    ''' <summary>Types the text into the cell's editor and ends the edit.</summary>
    Public Sub Type(view As DataGridView, row As Integer, column As String, text As String)
        view.CurrentCell = view.Rows(row).Cells(column)
        view.BeginEdit(True)
        view.EditingControl.Text = text
        view.EndEdit()
        Application.DoEvents()
    End Sub

    ''' <summary>Picks the text from the cell's drop-down list.</summary>
    Public Sub Pick(view As DataGridView, row As Integer, column As String, text As String)
        view.CurrentCell = view.Rows(row).Cells(column)
        view.BeginEdit(True)
        Application.DoEvents()
        Dim list = view.Controls.OfType(Of ComboBox)().Single(Function(c) c.Visible)
        list.DroppedDown = False
        list.SelectedIndex = list.FindStringExact(text)
        Application.DoEvents()
    End Sub

    ''' <summary>A mouse click on the cell, through the grid's own mouse handling.</summary>
    Public Sub Click(view As DataGridView, row As Integer, column As String)
        Dim rect = view.GetCellDisplayRectangle(view.Columns(column).Index, row, False)
        Dim at As New MouseEventArgs(MouseButtons.Left, 1, rect.X + rect.Width \ 2, rect.Y + rect.Height \ 2, 0)
        For Each handler In {"OnMouseDown", "OnMouseUp", "OnClick", "OnMouseClick"}
            GetType(DataGridView).GetMethod(handler, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(view, {at})
        Next
        Application.DoEvents()
    End Sub
End Module
