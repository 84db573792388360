Imports System.ComponentModel

''' <summary>
''' Watches the controls registered with SetHandleFormChanged and sets Changed when the user edits
''' any of them, unless the form is Loading its data.
''' </summary>
<ProvideProperty("HandleFormChanged", GetType(Control))>
Public Class cmpFormChanged
    Inherits Component
    Implements IExtenderProvider

    ''' <summary>
    ''' The controls now registered. GetHandleFormChanged reads this set, and SetHandleFormChanged
    ''' uses it to attach each handler once only.
    ''' </summary>
    Private ReadOnly mControls As New HashSet(Of Control)

    Public Sub New()
    End Sub

    Public Sub New(container As IContainer)
        ' When the designer passes the form's container, the component is disposed along with the
        ' form.
        container?.Add(Me)
    End Sub

    ''' <summary>
    ''' Once set, Changed stays True; nothing here clears it, so the form must reset it, for example
    ''' after saving. The form sets Loading while it fills the controls itself, so those edits are
    ''' not counted.
    ''' </summary>
    Public Property Changed As Boolean
    Public Property Loading As Boolean

    Public Function CanExtend(extendee As Object) As Boolean Implements IExtenderProvider.CanExtend
        ' Forms are excluded, so the HandleFormChanged property appears only on the controls
        ' inside a form.
        Return TypeOf extendee Is Control AndAlso Not TypeOf extendee Is Form
    End Function

    ''' <summary>
    ''' The Get and Set pair named after the property is what the ProvideProperty attribute
    ''' requires.
    ''' </summary>
    Public Function GetHandleFormChanged(control As Control) As Boolean
        Return mControls.Contains(control)
    End Function

    Public Sub SetHandleFormChanged(control As Control, value As Boolean)
        ' Returning early when nothing changes stops a second AddHandler, which would call the
        ' handler twice, and stops a RemoveHandler on a control that was never registered.
        If value = mControls.Contains(control) Then Return
        If value Then
            mControls.Add(control)
            AttachChange(control, True)
        Else
            mControls.Remove(control)
            AttachChange(control, False)
        End If
    End Sub

    Private Sub AttachChange(control As Control, attach As Boolean)
        ' Delegates made from the same method on the same instance compare equal, so RemoveHandler
        ' finds the handler that an earlier call added.
        Dim handler As EventHandler = AddressOf OnControlChanged
        ' A CheckBox or RadioButton is caught before the TextChanged fallback, because clicking
        ' one does not change its Text. A ComboBox listens both for a pick from its list and for
        ' typed text; a pick that raises both events only sets the flag twice.
        If TypeOf control Is CheckBox Then
            If attach Then AddHandler DirectCast(control, CheckBox).CheckedChanged, handler Else RemoveHandler DirectCast(control, CheckBox).CheckedChanged, handler
        ElseIf TypeOf control Is RadioButton Then
            If attach Then AddHandler DirectCast(control, RadioButton).CheckedChanged, handler Else RemoveHandler DirectCast(control, RadioButton).CheckedChanged, handler
        ElseIf TypeOf control Is DateTimePicker Then
            If attach Then AddHandler DirectCast(control, DateTimePicker).ValueChanged, handler Else RemoveHandler DirectCast(control, DateTimePicker).ValueChanged, handler
        ElseIf TypeOf control Is ComboBox Then
            If attach Then AddHandler DirectCast(control, ComboBox).SelectedIndexChanged, handler Else RemoveHandler DirectCast(control, ComboBox).SelectedIndexChanged, handler
            If attach Then AddHandler control.TextChanged, handler Else RemoveHandler control.TextChanged, handler
        Else
            If attach Then AddHandler control.TextChanged, handler Else RemoveHandler control.TextChanged, handler
        End If
    End Sub

    Private Sub OnControlChanged(sender As Object, e As EventArgs)
        If Not Loading Then Changed = True
    End Sub
End Class
