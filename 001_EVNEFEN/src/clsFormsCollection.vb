' Keeps a list of forms, and Add returns the same form it stored so the call can be used inline.
Option Strict On
Imports EVNEFEN.clsCCS

Public Class clsFormsCollection

    Inherits CollectionBase

    Public Function Add(ByVal FormObject As Form) As Form
        List.Add(FormObject)
        Return FormObject
    End Function

    Public Sub Remove(ByVal FormObject As Form)
        List.Remove(FormObject)
    End Sub

End Class
