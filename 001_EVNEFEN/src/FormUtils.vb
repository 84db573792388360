Imports System.Runtime.CompilerServices

''' <summary>
''' Radio buttons that carry their value in Tag, and clearing a page of input controls.
''' </summary>
Public Module FormUtils

    ''' <summary>
    ''' The Tag of the checked radio button in the container, or the default when none is checked.
    ''' </summary>
    <Extension>
    Public Function GetCheckedRadioButtonTagValue(Of T)(container As Control, defaultValue As T) As T
        Dim checkedButton = container.Controls.OfType(Of RadioButton)().FirstOrDefault(Function(rb) rb.Checked)
        If checkedButton Is Nothing OrElse checkedButton.Tag Is Nothing Then Return defaultValue
        Return CType(checkedButton.Tag, T)
    End Function

    ''' <summary>
    ''' Checks the radio button of the container whose Tag reads as the value.
    ''' </summary>
    Public Sub CheckRadioButtonByTagValue(container As Control, value As Object)
        For Each rb In container.Controls.OfType(Of RadioButton)()
            If String.Format("{0}", rb.Tag) = String.Format("{0}", value) Then rb.Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Empties the text boxes, unticks the check boxes and clears the combo box selections of the
    ''' container and everything inside it.
    ''' </summary>
    Public Sub ResetControls(container As Control)
        For Each ctrl As Control In container.Controls
            If TypeOf ctrl Is TextBoxBase Then
                ctrl.Text = ""
            ElseIf TypeOf ctrl Is CheckBox Then
                DirectCast(ctrl, CheckBox).Checked = False
            ElseIf TypeOf ctrl Is ComboBox Then
                DirectCast(ctrl, ComboBox).SelectedIndex = -1
            End If
            If ctrl.HasChildren Then ResetControls(ctrl)
        Next
    End Sub

End Module
