''' <summary>
''' Validate returns only a Boolean for an item; the details come back as an ErrorObject list
''' through a separate GetErrors call.
''' </summary>
Public Interface IFEWDataValidator(Of T)
    Function Validate(item As T) As Boolean

    Function GetErrors() As List(Of ErrorObject)

End Interface
