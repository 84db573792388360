''' <summary>
''' Anything that can print itself exposes one parameterless Print method.
''' </summary>
Public Interface IPrint
    Sub Print()
End Interface
